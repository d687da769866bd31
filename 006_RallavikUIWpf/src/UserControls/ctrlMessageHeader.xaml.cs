/*
 * Provides the header part of a message form, holding the original and copy recipients, the file
 * attachments and a Send button over one MessageHeaderInfo object. A DataBind overload swaps that
 * object in from a dialogue, a remittance or a treatment request, and it also becomes the
 * DataContext. The reciever dialogs, the delete buttons and the file picker all edit this same
 * field, and then the handlers rebind the lists or recompute the attachment size label. Sending is
 * not done here: the Send button only raises SendClicked, and the GUISetup methods hide or disable
 * parts of the control for each use.
 */
using Rallavik.UI.Wpf.Base;
using Rallavik.UI.Wpf.Windows;
using OPUS.BusinessLogic.Entities;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using Microsoft.Win32;
using System;
using System.ComponentModel;
using System.IO;
using System.Windows;
using System.Windows.Controls;

namespace Rallavik.UI.Wpf.UserControls
{
    /// <summary>
    /// Interaction logic for ctrlMessageHeader.xaml
    /// </summary>
    public partial class ctrlMessageHeader : ctrlBase
    {
        #region Members
        /// <summary>
        /// Shared state for every handler. The reciever buttons pass it by ref, so a dialog may
        /// replace the whole instance.
        /// </summary>
        private MessageHeaderInfo _messageHeaderInfo;
        /// <summary>
        /// Starts as true, so the XAML decides the initial button and lock state until SendAllowed
        /// is set to false.
        /// </summary>
        private bool _sendAllowed = true;
        /// <summary>
        /// Byte limit, 11,000,000, used both for a single picked file and for the total of all
        /// attachments.
        /// </summary>
        private double _maxFileSize = 11000000; //10,5 Mb
        #endregion

        #region Constructors
        public ctrlMessageHeader()
        {
            InitializeComponent();

            // Skipped in the designer, so there the header object stays null and the texts are not
            // translated.
            if (!DesignerProperties.GetIsInDesignMode(this))
            {
                Translate();
                 _messageHeaderInfo = new MessageHeaderInfo();

                // Only for Swedish remittance: third-party employees get the Send button disabled
                // and the lock image shown.
                if (OpusGlobal.Instance().IsSwedishRemittance())
                {
                    SendAllowed = OpusGlobal.Instance().ActiveEmployee.EmployeeType != EmployeeType.Thirdparty;             
                }
               
            }
            // Runs in both modes; it only fills DataContext if nothing has set it yet.
            DataBind();
        }
        #endregion

        #region Properties
        #region Events
        public event RoutedEventHandler SendClicked;
        #endregion

        /// <summary>
        /// Property for setting whether or not a remittance is being used.
        /// Default value is false
        /// </summary>
        public bool IsRemittance { get; set; }
        public bool PreselectCommunicationParty { get; set; }
       
        /// <summary>
        /// Sets the control state based on whether or not the attachment may be sent to the receiver.
        /// <value>bool allow</value>
        /// </summary>
        public bool SendAllowed
        {
            get
            {
                return _sendAllowed;
            }
            set
            {
                // An unchanged value returns early, so the button and image are touched only on a
                // real change.
                if (value == _sendAllowed) return;

                _sendAllowed = value;

                if (value)
                {
                    LockedImage.Visibility = Visibility.Hidden;
                    btnSend.IsEnabled = true;
                }
                else
                {
                    LockedImage.Visibility = Visibility.Visible;
                    btnSend.IsEnabled = false;
                }
            }
        }
        #endregion


        public MessageHeaderInfo GetMsgHeaderInfo()
        {
           
           return _messageHeaderInfo;

        }
        /// <summary>
        /// Builds a new header from the dialogue and makes it both the working object and the
        /// binding source.
        /// </summary>
        public void DataBind(Dialogue dialogue)
        {
            MessageHeaderInfo localInfo = new MessageHeaderInfo(dialogue);
            _messageHeaderInfo = localInfo;
            DataContext = localInfo;
        }

        /// <summary>
        /// DataBind remittance
        /// </summary>
        /// <param name="remInfo"></param>
        public void DataBind(RemittanceInfo remInfo)
        {
            // The DataContext is cleared before the new header is assigned.
            DataContext = null;
            MessageHeaderInfo mhi = new MessageHeaderInfo(remInfo);
            _messageHeaderInfo = mhi;
            DataContext = mhi;

        }
        /// <summary>
        /// Bind by Telemedicine tretament request
        /// </summary>
        internal void DataBind(TreatmentRequest treatmentRequest)
        {
            // Uses the request's own header object rather than building a new one.
            _messageHeaderInfo = treatmentRequest.MsgHeaderInfo;
            DataContext = _messageHeaderInfo;
        }
        private void DataBind()
        {
            if (DataContext == null) DataContext = _messageHeaderInfo;
        }

        /// <summary>
        /// Only forwards the click. Handling the actual send is left to whoever subscribes to
        /// SendClicked.
        /// </summary>
        private void btnSend_Click(object sender, RoutedEventArgs e)
        {
            if (SendClicked != null)
                SendClicked(sender, e);

        }
        /// <summary>
        /// The dialog type depends on Swedish remittance mode. Only the non-Swedish dialog gets
        /// PreselectCommunicationParty, and the call's true argument selects original recipients.
        /// </summary>
        private void btnTo_Click(object sender, RoutedEventArgs e)
        {
            ISelectRecieverDialogue frm;

            if (OpusGlobal.Instance().IsSwedishRemittance())
            {
               frm = new frmAddRecieversKI();
            }
            else 
            {
                frm = new frmAddRecievers(PreselectCommunicationParty);
            }

            frm.ShowDialouge(true, ref _messageHeaderInfo);
            // A closed dialog with no result, or with false, leaves the lists as they were.
            if (frm.DialogResult.HasValue)
            {
                if (frm.DialogResult.Value == true)
                { UpdateTxtFields(); }
            }
        }

        /// <summary>
        /// Same flow as btnTo_Click, but passes false for copy recipients and never preselects a
        /// communication party.
        /// </summary>
        private void btnCopy_Click(object sender, RoutedEventArgs e)
        {
            ISelectRecieverDialogue frm;

            if (OpusGlobal.Instance().IsSwedishRemittance())
            {
                frm = new frmAddRecieversKI();
            }
            else
            {
                frm = new frmAddRecievers(false);
            }

            frm.ShowDialouge(false, ref _messageHeaderInfo);
            if (frm.DialogResult.HasValue)
            {
                if (frm.DialogResult.Value == true)
                { UpdateTxtFields(); }
            }
        }
        /// <summary>
        /// Method for the delete button handling deleting of Copies from list of recipients.
        /// </summary>
        private void DeleteCopyRecipients_Click(object sender, RoutedEventArgs e)
        {
            // The button lives in a list item template, so its DataContext is the row's recipient
            // object.
            var remittance = ((Button)sender).DataContext;
            _messageHeaderInfo.MessageCopyRecipients.Remove((MessageRecipients)remittance);
        }
        /// <summary>
        /// Method for the delte button handling rdeleting of Originals Recipients from list of recipients
        /// </summary>
        private void DeleteOriginalRecipients_Click(object sender, RoutedEventArgs e)
        {
            var remittance = ((Button)sender).DataContext;
            _messageHeaderInfo.MessageOriginalRecipients.Remove((MessageRecipients)remittance);
        }
        /// <summary>
        /// Method for the delete button handling delting of attachments from a message.
        /// </summary>
        private void DeleteAttachements_Click(object sender, RoutedEventArgs e)
        {
            // Removing an attachment also recomputes the total size label and its visibility.
            var remittance = ((Button)sender).DataContext;
            _messageHeaderInfo.ListOfAttachements.Remove((Attachements)remittance);

            UpdateFileSize();
        }

        private void btnAddFile_Click(object sender, RoutedEventArgs e)
        {
            AddFile();
        }
        private void mnuSaveAttachement_Click(object sender, RoutedEventArgs e)
        {
            // The menu item's DataContext is the attachment row it was opened on.
            Attachements _Obj = (Attachements)((MenuItem)sender).DataContext;

            SaveAttachement(_Obj);
        }

        private void mnuOpenAttachement_Click(object sender, RoutedEventArgs e)
        {
            Attachements _Obj = (Attachements)((MenuItem)sender).DataContext;
            
            OpenAttachement(_Obj);
        }
        #region Helper Methods
        /// <summary>
        /// Reassigns ItemsSource so the lists follow whichever collections the header object now
        /// holds.
        /// </summary>
        private void UpdateTxtFields()
        {
            lstOriginalRecipients.ItemsSource = _messageHeaderInfo.MessageOriginalRecipients;
            lstCopyRecipients.ItemsSource = _messageHeaderInfo.MessageCopyRecipients;

        }
        private void AddFile()
        {
            OpenFileDialog dlg = new OpenFileDialog();
            // The dialog applies .txt as the default extension only when the user types a name
            // without one.
            dlg.DefaultExt = ".txt";
            dlg.Title = Properties.Resources.ctrlMessageHeaderInfo_attachFile;
            bool? result = dlg.ShowDialog();
            if (result == true)
            {
                Attachements file = new Attachements();
                FileInfo fileinfo = new FileInfo(dlg.FileName);
                file.FileSize = fileinfo.Length;
                // First check is per file and inclusive. For example, a file of exactly 11,000,000
                // bytes passes here and is then encoded.
                if (file.FileSize <= _maxFileSize)
                {
                    file.IssueDate = fileinfo.CreationTime;
                    file.GetMimeType(dlg.FileName);
                    // Every picked file gets message type "A" and the same fixed description text.
                    file.MsgType = "A";
                    file.Description = "This is a description of a file that has been attached";
                    file.EncodeWithString(dlg.FileName);
                    file.FileName = dlg.SafeFileName;

                    // The total limit is checked after the file has been encoded and added.
                    AddFileToList(file);
                    // Rebinding is done after each add, even if AddFileToList rolled the file
                    // back.
                    lstOfFiles.ItemsSource = _messageHeaderInfo.ListOfAttachements;
                    
                }
                else
                {
                    MessageBox.Show(Properties.Resources.ctrlMessageHeader_WarningMessage_FileSizeReached); 
                }
            }
        }

        /// <summary>
        /// Adds the file first so that CountByte includes it, then removes it again if the total is
        /// too large.
        /// </summary>
        private void AddFileToList(Attachements file)
        {
            _messageHeaderInfo.ListOfAttachements.Add(file);
            // Example: with 6,000,000 bytes already attached, a 5,000,000-byte file totals
            // 11,000,000, which is not below the limit, so it is removed and the warning shown.
            if (CountByte() == true)
            {
                UpdateFileSize();
            }
            else
            {
                _messageHeaderInfo.ListOfAttachements.Remove(file);
                MessageBox.Show(Properties.Resources.ctrlMessageHeader_WarningMessage_FileSizeReached); 
            }
        }
        
        private bool CountByte()
        {
            // Strict less-than, so the total must stay below 11,000,000 bytes, while a single file
            // may equal it in AddFile.
            return GetAttachmentsByteCount() < _maxFileSize;
        }

        /// <summary>
        /// Turns the byte total into a label using 1024-based units. 1,572,864 bytes gives "1.5
        /// MB", 2,048 gives "2 KB", and 0 keeps "0 Bytes".
        /// </summary>
        private void UpdateFileSize()
        {
           
            try
            {
                double bytes = GetAttachmentsByteCount();

                string content = "0 Bytes";

                 // Larger units are tested first, so each total gets exactly one unit, and the
                 // quotient is always at least 1.
                 if (bytes >= 1073741824.0)
                     content = String.Format("{0:##.##}", bytes / 1073741824.0) + " GB";
                 else if (bytes >= 1048576.0)
                     content = String.Format("{0:##.##}", bytes / 1048576.0) + " MB";
                 else if (bytes >= 1024.0)
                     content = String.Format("{0:##.##}", bytes / 1024.0) + " KB";
                 else if (bytes > 0 && bytes < 1024.0)
                     content = bytes.ToString() + " Bytes";

                lblFileSize.Content = content;
                
             }
             catch (Exception exc)
             {
                 // Any failure shows the full exception text in the label instead of a size.
                 lblFileSize.Content = exc.ToString();
             }

            // Runs after both the success and the failure path, so visibility always matches the
            // list count.
            ShowAttachmentInfo();
        }
       
        private void ShowAttachmentInfo()
        {
            // An empty list collapses the size panel, so it takes no layout space.
            if (_messageHeaderInfo.ListOfAttachements.Count > 0)
            {
                stkFileSizeInfo.Visibility = Visibility.Visible;
            }
            else
            {
                stkFileSizeInfo.Visibility = Visibility.Collapsed;
            }
        }

        /// <summary>
        /// For each attachment, the decoded content length is counted when it exists. Otherwise the
        /// stored FileSize is used, as for a file just picked from disk.
        /// </summary>
        private double GetAttachmentsByteCount()
        {
            double totalByteCount = 0;
            foreach (Attachements file in _messageHeaderInfo.ListOfAttachements)
            {
                if (file.DecodedAttachment==null)
                {
                    totalByteCount += file.FileSize;
                }
                else
                {
                    totalByteCount += file.DecodedAttachment.Length;
                }
            }
           return totalByteCount;
        }
        /// <summary>
        /// used for Saving an attachment to the local disk
        /// </summary>
        private void SaveAttachement(Attachements att)
        {
            // The attachment is decoded before the dialog is shown.
            att.AttachmentDecoder();
            SaveFileDialog fd = new SaveFileDialog();
                string mimetype = att.MimeType;
                // Only JPEG and PDF get a file type filter. Any other MIME type leaves the dialog
                // without one.
                switch (mimetype)
                {
                    case "image/jpeg":
                        fd.Filter = "jpg files|*.jpg";
                        break;
                    case "application/pdf":
                        fd.Filter = "pdf files|*.pdf";
                        break;
                    default:
                        break;
                }
                fd.Title = Properties.Resources.ctrlMessageHeaderInfo_specifyDestinationFileName;
                fd.FilterIndex = 1;
                fd.OverwritePrompt = true;
                fd.FileName = att.FileName;
                bool? result = fd.ShowDialog();
                if (result == true)
                {
                    // Writes only if the user confirmed the dialog. OverwritePrompt has already
                    // asked about replacing an existing file.
                    att.SaveAttachment(fd.FileName);
                }
        }
        /// <summary>
        /// Used for opening an attachment
        /// </summary>
        /// <param name="attachment"></param>
        private void OpenAttachement(Attachements attachment)
        {
            // The attachment is converted to FileData and passed to the global file handler, which
            // opens it.
            FileData file = attachment.ConvertToFileData();

            OpusGlobal.Instance().OpenFileManagement(file);
        }
        #endregion

        #region GUI
        /// <summary>
        /// Read-only view of a treatment request: only the original recipient list stays visible,
        /// and it is disabled.
        /// </summary>
        internal void GUISetupReadOnly_TreatmentRequests()
        {
            btnTo.IsEnabled = false;
            btnCopy.Visibility = Visibility.Collapsed;
            btnAddFile.Visibility= Visibility.Collapsed;
            btnSend.Visibility = Visibility.Collapsed;
            lstCopyRecipients.Visibility= Visibility.Collapsed;
            lstOfFiles.Visibility = Visibility.Collapsed;
            lstOriginalRecipients.IsEnabled = false;
        }
        /// <summary>
        /// New treatment request: copies and attachments are hidden, while the To and Send buttons
        /// stay usable.
        /// </summary>
        internal void GUISetupCreateNew_TreatmentRequests()
        {
           
            btnCopy.Visibility = Visibility.Collapsed;
            btnAddFile.Visibility = Visibility.Collapsed;           
            lstCopyRecipients.Visibility = Visibility.Collapsed;
            lstOfFiles.Visibility = Visibility.Collapsed;         
        }

        /// <summary>
        /// Disables controls but keeps them all visible. btnSend is disabled directly, which does
        /// not change _sendAllowed.
        /// </summary>
        internal void GUISetupReadOnly_Default()
        {
            btnTo.IsEnabled = false;
            btnCopy.IsEnabled = false;
            btnAddFile.IsEnabled = false;
            btnSend.IsEnabled = false;
            lstOriginalRecipients.IsEnabled = false;

            
        }
        #endregion

        /// <summary>
        /// Called from the constructor outside the designer, so the button and label texts come
        /// from the resources.
        /// </summary>
        private void Translate()
        {
            btnTo.Content = Properties.Resources.ctrlMessageHeader_btnTo;
            btnCopy.Content = Properties.Resources.ctrlMessageHeader_btnCopy;
            btnAddFile.Content = Properties.Resources.ctrlMessageHeader_btnAddFile;
            btnSend.Content = Properties.Resources.ctrlMessageHeader_btnSend;
            lblTotalFileSize.Content = Properties.Resources.ctrlMessageHeader_lblTotalFileSize_Content;

        }

    }
}
