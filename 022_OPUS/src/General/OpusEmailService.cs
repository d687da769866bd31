/*
 * Queues outgoing emails, saves each one as an email history record with its booking link and
 * attachments, sends them over SMTP and writes audit entries. The constructor reads the first row
 * of the settings DataSet's "EmailSetting" table, and checkSettings later validates those values.
 * Add refuses to queue anything while checkSettings reports an error. send() saves every queued
 * email first, then rebuilds each message from the saved rows and sends it, and the first
 * exception stops the run. Send() saves and sends one email at a time and returns a result for
 * each queue index. Both swap the global web proxy while a proxy server and port are configured.
 */
using System;
using System.Collections;
using System.Text;
using System.Text.RegularExpressions;
using System.Data;
using System.Windows.Forms;
using System.Net.Mail;
using System.Net;
using OPUS.Crypto;
using OPUS.DataAccess.Main;
using OPUS.Main;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Properties;
using System.Collections.Generic;

namespace OPUS.General
{
    public class OpusEmailService
    {
        /// <summary>
        /// Handed to every EmailModifier this class creates, so saving a history record and marking
        /// it sent both use the caller's login.
        /// </summary>
        private LoginInfo _loginInfo;

        private string _smtpServer;
        private string _sender;
        private string _senderEmail;
        
        /// <summary>
        /// Filled from the semicolon-separated BCC setting and exposed through BCCAddresses, so
        /// callers can add to it; Add checks each entry again before copying it into a message.
        /// </summary>
        private List<string> bccMailAddresses = new List<string>();
        /// <summary>
        /// Same as the BCC list but for the CC setting; exposed through CCAddresses.
        /// </summary>
        private List<string> ccMailAddresses = new List<string>();
        
        /// <summary>
        /// Queue of scheduled emails. A message's position in this list is the index Add returns,
        /// the index the attachment overload writes to, and the first value of each tuple Send()
        /// returns.
        /// </summary>
        private List<OpusEmailClass> _opusEmails;

        /// <summary>
        /// Reset at the start of send() and Send(); send() increments it once per email handed to
        /// the SMTP client.
        /// </summary>
        private short _previousSentItems;
        /// <summary>
        /// Starts at 25 in the constructor and is replaced by SMTPPort when that column is not
        /// DBNull; GetSmtpClient applies it only when _useVerification is true.
        /// </summary>
        private short _port;
        private string _username;
        private string _password;
        private bool _useVerification;
        private bool _requireSSL;

        /// <summary>
        /// Keys are the negative codes -1 to -6 that checkSettings adds, and values are the
        /// matching resource messages. Each checkSettings call clears it first, so a repeated key
        /// cannot make Hashtable.Add throw.
        /// </summary>
        private Hashtable errors = new Hashtable();
        
        /// <summary>
        /// Row count of the EmailSetting table; 0 means no settings row, which checkSettings
        /// reports as code -1.
        /// </summary>
        private int _settings;

        /// <summary>
        /// The proxy is used only when this is non-empty and _proxyPort is non-zero; checkSettings
        /// flags code -6 when just one of the two is set.
        /// </summary>
        private string _proxyServer;
        private short _proxyPort;

        private IAuditService _audit;

        /// <summary>
        /// The defaults are assigned before loadSettings, so a DBNull SMTPPort leaves the port at
        /// 25.
        /// </summary>
        public OpusEmailService(DataSet settings, LoginInfo loginInfo, IAuditService audit)
        {
            _port = 25;
            _previousSentItems = 0;
            _opusEmails = new List<OpusEmailClass>();
            _loginInfo = loginInfo;
            _audit = audit;
            loadSettings(settings);
        }

        /// <summary>
        /// Reads only the first EmailSetting row. The DataSet must contain a table with that name,
        /// or the Rows access throws. With no rows, the string fields become empty, which makes
        /// checkSettings fail, and _requireSSL keeps its default false.
        /// </summary>
        private void loadSettings(DataSet ds)
        {
            DataRow dr = null;
            _settings = ds.Tables["EmailSetting"].Rows.Count;
            if (_settings > 0)
            {
                dr = ds.Tables["EmailSetting"].Rows[0];

                _sender = Functions.NotDBNullString(dr["Sendername"]);
                _senderEmail = Functions.NotDBNullString(dr["SenderEmail"]);
                _smtpServer = Functions.NotDBNullString(dr["SMTPServer"]);
                _useVerification = Functions.NotDBNullBool(dr["UseVerification"]);
                _requireSSL = Functions.NotDBNullBool(dr["RequireSSL"]);
                _username = Functions.NotDBNullString(dr["SMTPUsername"]);
                _proxyServer = Functions.NotDBNullString(dr["ProxyServer"]);
                _proxyPort = Functions.NotDBNullShort(dr["ProxyPort"]);
                // The stored password is a byte array. It is turned into a string with the
                // platform default encoding and then decrypted with Blowfish; a DBNull password
                // becomes "".
                if (dr["SMTPPassword"] != System.DBNull.Value)
                {
                    byte[] encoded = (byte[])dr["SMTPPassword"];
                    string sEncoded = Encoding.Default.GetString(encoded);
                    _password = Blowfish.Decrypt("BLOWFISH_KEY_PLACEHOLDER", sEncoded);
                }
                else
                {
                    _password = "";
                }

                if (dr["SMTPPort"] != System.DBNull.Value)
                {
                    // short.Parse throws for non-numeric text or for values outside -32768..32767,
                    // which makes the constructor fail.
                    _port = short.Parse(dr["SMTPPort"].ToString());
                }

                if (dr["BCC"] != System.DBNull.Value)
                {
                    bccMailAddresses.AddRange(dr["BCC"].ToString().Split(";".ToCharArray()));
                }
                if (dr["CC"] != System.DBNull.Value)
                {
                    ccMailAddresses.AddRange(dr["CC"].ToString().Split(";".ToCharArray()));
                }
            }
            else
            {
                // Empty strings rather than nulls keep the == "" tests in checkSettings and the
                // proxy test in send/Send working.
                _sender = "";
                _senderEmail = "";
                _smtpServer = "";
                _useVerification = false;
                _username = "";
                _password = "";
                _proxyServer = "";
                _proxyPort = 0;
            }
        }

        public int GetEmailsToSend()
        {
            if (_opusEmails == null)
            {
                return 0;
            }
            return _opusEmails.Count;
        }

        /// <summary>
        /// Returns the new queue index, or -1 when the settings are invalid, the recipient fails
        /// the address pattern, or building the MailMessage throws. Nothing is queued in those
        /// cases. Example: with two emails already queued, a valid call returns 2.
        /// </summary>
        public int Add(string to, string subject, string body, EmailExtraInfo extraInfo)
        {
            if (!checkSettings())
            {
                return -1;
            }

            if (!checkEmailAddress(to))
            {
                return -1;
            }

            int returnCode = -1;
            if (to.Trim() == "")
            {
                return returnCode;
            }

            try
            {
                // The MailAddress parsing in To.Add and in From can throw FormatException; the
                // catch below turns that into -1.
                MailMessage eMailMessage = new MailMessage();
                eMailMessage.To.Add(to);
                // The configured CC and BCC lists are copied into every message, and invalid
                // entries are skipped without any error.
                foreach (string email in BCCAddresses)
                {
                    if (checkEmailAddress(email))
                    {
                        eMailMessage.Bcc.Add(email);
                    }
                }
                foreach (string email in CCAddresses)
                {
                    if (checkEmailAddress(email))
                    {
                        eMailMessage.CC.Add(email);
                    }
                }
                eMailMessage.From = new MailAddress(_senderEmail);
                eMailMessage.Subject = subject;
                eMailMessage.Body = body;
                // Fixed custom header added to every message this method builds. Messages that
                // send() rebuilds from saved rows do not carry it.
                eMailMessage.Headers.Add("X-Opus-IkkeSensitiv", "1.O.2");

                OpusEmailClass opusMail = new OpusEmailClass();
                opusMail.MailMessage = eMailMessage;
                opusMail.ExtraInfo = extraInfo;
                // Created and Status are copied into the EmailHistory row by
                // ConvertEmailsToDataSet; Status is saved as its int value.
                opusMail.Created = DateTime.Now;
                opusMail.Status = Email_Status.Scheduled;

                _opusEmails.Add(opusMail);
                returnCode = _opusEmails.IndexOf(opusMail);
            }
            catch (Exception)
            {
                return -1;
            }
            return returnCode;
        }

        /// <summary>
        /// Queues the email through the first Add, then attaches each file path to the message at
        /// the returned index. If attaching throws, the method returns -1, but the message stays
        /// queued with the attachments added so far. A null attachmentList also ends in that catch.
        /// </summary>
        public int Add(string to, string subject, string body, string[] attachmentList, EmailExtraInfo extraInfo)
        {
            string m_strSOAPEnvelope = string.Empty;
            int returnCode = Add(to, subject, body, extraInfo);            
            try
            {
                if (returnCode > -1)
                {                   
                    for (int i = 0; i < attachmentList.Length; i++)
                    {
                       Attachment attachment = new Attachment(attachmentList[i], System.Net.Mime.MediaTypeNames.Application.Octet);
                        // A name that has non-ASCII characters or is over 41 UTF-8 bytes fails the
                        // check, and the attachment is rebuilt through AttachmentHelper with
                        // Base64 transfer encoding.
                        if (!CheckFileNameNonACSIIAndLenght(attachment.Name))
                            attachment = AttachmentHelper.CreateAttachment(attachmentList[i], m_strSOAPEnvelope, System.Net.Mime.TransferEncoding.Base64);
                        // The file's creation, write and access times go into the
                        // Content-Disposition; ConvertEmailsToDataSet later saves CreationDate as
                        // FileCreationDate.
                        System.Net.Mime.ContentDisposition disposition = attachment.ContentDisposition;
                        disposition.CreationDate = System.IO.File.GetCreationTime(attachmentList[i]);
                        disposition.ModificationDate = System.IO.File.GetLastWriteTime(attachmentList[i]);
                        disposition.ReadDate = System.IO.File.GetLastAccessTime(attachmentList[i]);
                        _opusEmails[returnCode].MailMessage.Attachments.Add(attachment);
                    }
                }
                return returnCode;
            }
            catch (Exception)
            {
                return -1;
            }
        }

        /// <summary>
        /// Keeps only characters with codes 0..127 and compares the kept count with the full
        /// length, so any non-ASCII character fails. When every character is ASCII, the UTF-8 byte
        /// count equals the length. Example: "report.pdf" has 10 bytes and passes; a 42-character
        /// ASCII name fails; "æ.pdf" fails.
        /// </summary>
        private bool CheckFileNameNonACSIIAndLenght(string dataName)
        {
            int byteCount = System.Text.Encoding.UTF8.GetByteCount(dataName);
            Char[] charArray = dataName.ToCharArray();
            string nonAcsiiChars = "";
            foreach (Char c in charArray)
            {
                int d = System.Convert.ToInt32(c);
                if (d <= 127 && d >= 0)
                {
                    nonAcsiiChars += c;
                }
            }

            if (byteCount > 41 || nonAcsiiChars.Length != dataName.Length)
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Sends the whole queue in two phases: SaveEmails stores every email and returns the saved
        /// rows, then each saved row is turned back into a MailMessage and sent. An exception stops
        /// the loop, and emails saved but not yet sent stay unmarked. The queue is not emptied
        /// here, so calling again without clear() saves and sends the same emails again. Returns
        /// how many emails were sent.
        /// </summary>
        public int send()
        {

            _previousSentItems = 0;
            if (_opusEmails.Count < 1)
            {
                return 0;
            }

            bool setProxyServer = false;
            // The current global proxy is kept so the finally block can restore it even when
            // saving or sending throws.
            IWebProxy beforeSettingProxy = GlobalProxySelection.Select;
            if (_proxyServer != "" && _proxyPort != 0)
            {
                GlobalProxySelection.Select = new WebProxy(_proxyServer, _proxyPort);
                setProxyServer = true;
            }

            try
            {
                // Every email is persisted before the first send. The returned rows carry the IDs
                // read back from SaveEmail, not the temporary row numbers.
                DataSet emailHistories = SaveEmails(_opusEmails);
                SmtpClient smtpClient = GetSmtpClient();

                foreach (DataRow email in emailHistories.Tables["EmailHistory"].Rows)
                {
                    int emailId = (int)email["ID"];
                    // With no file-item links, this single Guid.Empty comparison stays the filter.
                    // With links, it is replaced by an OR of GUID comparisons, for example
                    // "FileItemGUID = 'g1' OR FileItemGUID = 'g2'" for two links.
                    string whereStatment = "FileItemGUID = '" + Guid.Empty.ToString() + "'";
                    DataRow[] filesWithAttachment = emailHistories.Tables["lnkEmailHistoryFileItem"].Select("EmailHistory_ID = " + emailId.ToString());
                    if (filesWithAttachment.Length > 0)
                    {
                        List<string> fileItemsGUIDs = new List<string>();
                        foreach (DataRow fileItem in filesWithAttachment)
                        {
                            fileItemsGUIDs.Add("FileItemGUID = '" + fileItem["FileItem_GUID"].ToString() + "'");
                        }
                        whereStatment = string.Join(" OR ", fileItemsGUIDs);
                    }
                    DataRow[] attachments = emailHistories.Tables["Attachments"].Select(whereStatment);
                    MailMessage completeEmail = ConvertDataRowToMailMessage(email, attachments);
                    // The email is marked sent and audited only after SmtpClient.Send returns, so
                    // a failed send leaves the saved row in its saved status.
                    smtpClient.Send(completeEmail);
                    SetEmailAsSent(email);
                    int customerId = GetCustomerIDFromEmail(email);
                    WriteAuditLogSentEmail(customerId, emailId);
                    _previousSentItems++;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                if (setProxyServer)
                {
                    GlobalProxySelection.Select = beforeSettingProxy;
                }
            }

            return _previousSentItems;
        }

        /// <summary>
        /// Returns 0 for a DBNull Customer_ID; this value is what the audit log records as the
        /// patient ID.
        /// </summary>
        private int GetCustomerIDFromEmail(DataRow email)
        {
            if (email["Customer_ID"] == System.DBNull.Value)
            {
                return 0;
            }
            return (int)email["Customer_ID"];
        }

        /// <summary>
        /// Rebuilds a MailMessage from a saved EmailHistory row. The int priority is cast back to
        /// MailPriority, and the address columns hold the collections' text form, which
        /// To/CC/Bcc.Add parse again. Each attachment is read from its saved bytes through a
        /// MemoryStream and named by FileTitle.
        /// </summary>
        private MailMessage ConvertDataRowToMailMessage(DataRow email, DataRow[] attachments)
        {
            MailMessage eMailMessage = new MailMessage();
            eMailMessage.Priority = (MailPriority)(int)email["Priority"];
            eMailMessage.To.Add(email["ReceiverTo"].ToString());
            if (email["ReceiverCc"] != System.DBNull.Value)
            {
                eMailMessage.CC.Add(email["ReceiverCc"].ToString());
            }

            if (email["ReceiverBcc"] != System.DBNull.Value)
            {
                eMailMessage.Bcc.Add(email["ReceiverBcc"].ToString());
            }

            eMailMessage.From = new MailAddress(email["Sender"].ToString());
            eMailMessage.Subject = email["Subject"].ToString();
            eMailMessage.Body = email["Message"].ToString();
            foreach (DataRow attachment in attachments)
            {
                var fileStream = new System.IO.MemoryStream((byte[])attachment["Attachment"]);
                eMailMessage.Attachments.Add(new Attachment(fileStream, attachment["FileTitle"].ToString()));
            }
            return eMailMessage;
        }

        /// <summary>
        /// Stamps the saved row, identified by its ID, with the current local time and the Sent
        /// status.
        /// </summary>
        private void SetEmailAsSent(DataRow email)
        {
            EmailModifier emailM = new EmailModifier();
            emailM.LoginInfo = _loginInfo;
            emailM.SetEmailAsSent((int)email["ID"], DateTime.Now, (int)Email_Status.Sent);
        }

        /// <summary>
        /// Saves each email separately. The schema is cloned without rows, and the email's history
        /// row, booking links, attachment rows and file links are copied in.
        /// EmailModifier.SaveEmail stores the set, and its result is merged into one DataSet that
        /// holds every saved email. Exceptions are rethrown to the caller.
        /// </summary>
        private DataSet SaveEmails(List<OpusEmailClass> opusEmails)
        {

            try
            {
                DataSet eHs = ConvertEmailsToDataSet(opusEmails);
                DataSet newEHs = PrepareDataSetEmailHistory();

                EmailModifier emailM = new EmailModifier();
                emailM.LoginInfo = _loginInfo;

                foreach (DataRow eH in eHs.Tables["EmailHistory"].Rows)
                {
                    // DataSet.Clone copies tables, columns and relations but not rows, so singleEH
                    // starts empty with the same constraints.
                    DataSet singleEH = eHs.Clone();
                    int emailID = (int)eH["ID"];
                    singleEH.Tables["EmailHistory"].Rows.Add(eH.ItemArray);
                    foreach (DataRow eHB in eHs.Tables["lnkEmailHistoryBooking"].Select("EmailHistory_ID = " + emailID.ToString()))
                    {
                        singleEH.Tables["lnkEmailHistoryBooking"].Rows.Add(new object[] { eHB["Booking_ID"], eHB["EmailHistory_ID"] });
                    }

                    int attachmentsCount = 0;
                    foreach (DataRow eHF in eHs.Tables["lnkEmailHistoryFileItem"].Select("EmailHistory_ID = " + emailID.ToString()))
                    {
                        object[] fileItemLink = new object[] { eHF["FileItem_GUID"], eHF["EmailHistory_ID"] };
                        Guid fileItemGuid = (Guid)eHF["FileItem_GUID"];
                        // Attachment rows are added before their link row. The
                        // EmailHistory_Attachments relation makes Attachments the parent of
                        // lnkEmailHistoryFileItem, and the enforced foreign key rejects a link
                        // whose GUID has no attachment yet.
                        foreach (DataRow attachment in eHs.Tables["Attachments"].Select("FileItemGUID = '" + fileItemGuid.ToString() + "'"))
                        {
                            singleEH.Tables["Attachments"].Rows.Add(new object[] { attachment["FileItemGUID"], attachment["Attachment"], 
                                                                                        attachment["FileTitle"], attachment["FileType"],
                                                                                        attachment["FileAuthor"], attachment["FileCreationDate"],
                                                                                        attachment["Comments"]});
                        }
                        singleEH.Tables["lnkEmailHistoryFileItem"].Rows.Add(fileItemLink);
                    }

                    // The result of SaveEmail replaces the local set; it is the source for the
                    // merged rows and the saved ID.
                    singleEH = emailM.SaveEmail(singleEH);
                    newEHs.Merge(singleEH);
                    // AcceptChanges marks the merged rows Unchanged, so the returned set holds
                    // saved data, not pending inserts.
                    newEHs.AcceptChanges();
                    // The ID is read from the saved set rather than the temporary row number used
                    // in ConvertEmailsToDataSet.
                    emailID = (int)singleEH.Tables["EmailHistory"].Rows[0]["ID"];
                    int customerId = GetCustomerIDFromEmail(eH);
                    WriteAuditLogCreatedEmail(customerId, emailID, attachmentsCount);
                }
                return newEHs;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Builds the empty schema shared by the conversion and saving steps. Each Relations.Add
        /// also puts a unique constraint on the parent column (EmailHistory.ID and
        /// Attachments.FileItemGUID) and a foreign key on the child column, so rows must be added
        /// parents first.
        /// </summary>
        private DataSet PrepareDataSetEmailHistory()
        {
            DataSet ds = new DataSet();

            ds.Tables.Add(PrepareDataTableEmailHistory());
            ds.Tables.Add(PrepareDataTablelnkEmailHistoryBooking());
            ds.Tables.Add(PrepareDataTableAttachments());
            ds.Tables.Add(PrepareDataTableLnkEmailHistoryFileItem());

            ds.Relations.Add("lnkEmailHistoryBooking", ds.Tables["EmailHistory"].Columns["ID"],
                        ds.Tables["lnkEmailHistoryBooking"].Columns["EmailHistory_ID"]);
            ds.Relations.Add("lnkEmailHistoryFileItem", ds.Tables["EmailHistory"].Columns["ID"],
                        ds.Tables["lnkEmailHistoryFileItem"].Columns["EmailHistory_ID"]);
            ds.Relations.Add("EmailHistory_Attachments", ds.Tables["Attachments"].Columns["FileItemGUID"],
                        ds.Tables["lnkEmailHistoryFileItem"].Columns["FileItem_GUID"]);

            return ds;
        }

        /// <summary>
        /// Sent has no value when the row is created; it is filled later through
        /// EmailModifier.SetEmailAsSent.
        /// </summary>
        private DataTable PrepareDataTableEmailHistory()
        {
            return new DataTable
            {
                TableName = "EmailHistory",
                Columns = 
                { 
                    {"ID", typeof(int)},
                    {"Priority", typeof(int)},                    
                    {"Type", typeof(int)},
                    {"ReceiverTo", typeof(string)},
                    {"ReceiverCc", typeof(string)},                    
                    {"ReceiverBcc", typeof(string)},
                    {"Sender", typeof(string)},
                    {"Subject", typeof(string)},    
                    {"Message", typeof(string)},  
                    {"Created", typeof(DateTime)},
                    {"Sent", typeof(DateTime)},
                    {"Status", typeof(int)},
                    {"Customer_ID", typeof(int)},                    
                    {"Business_ID", typeof(int)},    
                    {"Employee_ID", typeof(int)},      
                    {"User_ID", typeof(int)} 
                }
            };
        }

        /// <summary>
        /// One row per attachment file, keyed by FileItemGUID, which must be unique because it is a
        /// relation parent.
        /// </summary>
        private DataTable PrepareDataTableAttachments()
        {
            return new DataTable
            {
                TableName = "Attachments",
                Columns = 
                { 
                    {"FileItemGUID", typeof(Guid)},
                    {"Attachment", typeof(byte[])},
                    {"FileTitle", typeof(string)},                    
                    {"FileType", typeof(string)},
                    {"FileAuthor", typeof(string)},                    
                    {"FileCreationDate", typeof(DateTime)},
                    {"Comments", typeof(string)}
                }
            };
        }

        /// <summary>
        /// Links attachment GUIDs to email history IDs.
        /// </summary>
        private DataTable PrepareDataTableLnkEmailHistoryFileItem()
        {
            return new DataTable
            {
                TableName = "lnkEmailHistoryFileItem",
                Columns = 
                { 
                    {"FileItem_GUID", typeof(Guid)},
                    {"EmailHistory_ID", typeof(int)}
                }
            };
        }

        /// <summary>
        /// Links a booking ID to an email history ID; ConvertEmailsToDataSet adds at most one per
        /// email.
        /// </summary>
        private DataTable PrepareDataTablelnkEmailHistoryBooking()
        {
            return new DataTable
            {
                TableName = "lnkEmailHistoryBooking",
                Columns = 
                { 
                    {"Booking_ID", typeof(int)},
                    {"EmailHistory_ID", typeof(int)}
                }
            };
        }

        /// <summary>
        /// Turns the queued emails into rows with temporary keys. An email's ID is its position in
        /// the list, so the third email gets ID 2. Attachment GUIDs come from one counter that runs
        /// across all emails, so they do not repeat within the set. Example: emails with 2 and 1
        /// attachments get counters 0, 1 and 2.
        /// </summary>
        private DataSet ConvertEmailsToDataSet(List<OpusEmailClass> opusEmails)
        {
            DataSet eHs = PrepareDataSetEmailHistory();
            int rowNumber = 0;
            int countFiles = 0;
            foreach (OpusEmailClass opusM in opusEmails)
            {
                DataRow newEH = eHs.Tables["EmailHistory"].NewRow();
                newEH["ID"] = rowNumber;
                newEH["Priority"] = (int)opusM.MailMessage.Priority;
                newEH["ReceiverTo"] = opusM.MailMessage.To;
                // CC and Bcc are stored only when their text form is not blank; otherwise the
                // columns stay DBNull, and ConvertDataRowToMailMessage tests for that.
                if (!string.IsNullOrWhiteSpace(opusM.MailMessage.CC.ToString()))
                {
                    newEH["ReceiverCc"] = opusM.MailMessage.CC;
                }
                if (!string.IsNullOrWhiteSpace(opusM.MailMessage.Bcc.ToString()))
                {
                    newEH["ReceiverBcc"] = opusM.MailMessage.Bcc;
                }
                newEH["Sender"] = opusM.MailMessage.From;
                newEH["Subject"] = opusM.MailMessage.Subject;
                newEH["Message"] = opusM.MailMessage.Body;
                newEH["Created"] = opusM.Created;
                newEH["Status"] = opusM.Status;
                newEH["Type"] = (int)opusM.ExtraInfo.Type;
                // A missing customer ID is stored as DBNull, which GetCustomerIDFromEmail later
                // reads as 0.
                if (opusM.ExtraInfo.CustomerID.HasValue)
                {
                    newEH["Customer_ID"] = opusM.ExtraInfo.CustomerID;
                }
                else
                {
                    newEH["Customer_ID"] = System.DBNull.Value;
                }
                newEH["Business_ID"] = opusM.ExtraInfo.BusinessID;
                newEH["Employee_ID"] = opusM.ExtraInfo.EmployeeID;
                newEH["User_ID"] = opusM.ExtraInfo.UserID;

                eHs.Tables["EmailHistory"].Rows.Add(newEH);

                // A BookingID of -1 means the email has no booking link row.
                if (opusM.ExtraInfo.BookingID != -1)
                {
                    DataRow newELB = eHs.Tables["lnkEmailHistoryBooking"].NewRow();
                    newELB["EmailHistory_ID"] = rowNumber;
                    newELB["Booking_ID"] = opusM.ExtraInfo.BookingID;
                    eHs.Tables["lnkEmailHistoryBooking"].Rows.Add(newELB);
                }

                //attachments
                if (opusM.MailMessage.Attachments.Count != 0)
                {
                    foreach (Attachment attachment in opusM.MailMessage.Attachments)
                    {
                        // Reads the whole content stream and then rewinds it to 0. Send() sends
                        // this same MailMessage after saving, and without the rewind it would find
                        // the stream at its end.
                        byte[] fileContent = new byte[attachment.ContentStream.Length];
                        attachment.ContentStream.Read(fileContent, 0, (int)attachment.ContentStream.Length);
                        attachment.ContentStream.Position = 0;
                        // create attachment
                        Guid newFileItemGuid = IntToGuid(countFiles);
                        // FileType is the extension without its dot, so "report.pdf" gives "pdf"
                        // and a name with no extension gives "".
                        string ext = System.IO.Path.GetExtension(attachment.Name);
                        string fileType = "";
                        if (ext.Length > 0)
                        {
                            fileType = ext.Substring(1);
                        }
                        DataRow newAtt = eHs.Tables["Attachments"].NewRow();
                        newAtt["FileItemGUID"] = newFileItemGuid;
                        newAtt["Attachment"] = fileContent;
                        newAtt["FileTitle"] = attachment.Name;
                        newAtt["FileType"] = fileType;
                        newAtt["FileAuthor"] = opusM.ExtraInfo.EmployeeName;
                        newAtt["FileCreationDate"] = attachment.ContentDisposition.CreationDate;
                        newAtt["Comments"] = "Email attachment";

                        eHs.Tables["Attachments"].Rows.Add(newAtt);

                        // link email history to attachment
                        DataRow newELF = eHs.Tables["lnkEmailHistoryFileItem"].NewRow();
                        newELF["FileItem_GUID"] = newFileItemGuid;
                        newELF["EmailHistory_ID"] = rowNumber;
                        eHs.Tables["lnkEmailHistoryFileItem"].Rows.Add(newELF);
                        countFiles++;
                    }
                }

                rowNumber++;
            }
            return eHs;
        }

        /// <summary>
        /// Copies the int's bytes from BitConverter into the first four bytes of an otherwise zero
        /// 16-byte array. Example on a little-endian machine: 1 becomes
        /// 00000001-0000-0000-0000-000000000000.
        /// </summary>
        private Guid IntToGuid(int id)
        {
            var bytes = new byte[16];
            BitConverter.GetBytes(id).CopyTo(bytes, 0);
            return new Guid(bytes);
        }

        /// <summary>
        /// The port, SSL flag and credentials are applied only when verification is on; otherwise
        /// the client keeps its own defaults for port and SSL.
        /// DotNetVersionHelper.SetSSLProtocolVersion runs before each client is created.
        /// </summary>
        private SmtpClient GetSmtpClient()
        {
            DotNetVersionHelper.SetSSLProtocolVersion();
            SmtpClient smtpClient = new SmtpClient(_smtpServer);
            if (_useVerification)
            {
                smtpClient.EnableSsl = _requireSSL;
                if (_port > 0)
                {
                    smtpClient.Port = _port;
                }
                smtpClient.Credentials = new NetworkCredential(_username, _password);
            }
            return smtpClient;
        }

        /// <summary>
        /// Handles each queued email on its own: it saves the email, sends the original MailMessage
        /// rather than a rebuilt one, then marks it sent and audits it. A failure at any step is
        /// caught and reported as (index, exception text, false), and the loop moves on to the next
        /// email.
        /// </summary>
        public List<Tuple<int, string, bool>> Send()
        {
            List<Tuple<int, string, bool>> allResult = new List<Tuple<int, string, bool>>();
            _previousSentItems = 0;
            if (_opusEmails.Count > 0)
            {
                bool setProxyServer = false;
                IWebProxy beforeSettingProxy = GlobalProxySelection.Select;
                if (_proxyServer != "" && _proxyPort != 0)
                {
                    GlobalProxySelection.Select = new WebProxy(_proxyServer, _proxyPort);
                    setProxyServer = true;
                }

                SmtpClient smtpClient = GetSmtpClient();
                for (int i = 0; i < _opusEmails.Count; i++)
                {
                    try
                    {
                        List<OpusEmailClass> opusMail = new List<OpusEmailClass>();
                        opusMail.Add(_opusEmails[i]);
                        DataSet emailHistories = SaveEmails(opusMail);
                        smtpClient.Send(_opusEmails[i].MailMessage);
                        // The success tuple is added before the email is marked sent. If
                        // SetEmailAsSent or the audit call throws, the same index also gets a
                        // false tuple.
                        allResult.Add(new Tuple<int, string, bool>(i, "", true));
                        SetEmailAsSent(emailHistories.Tables["EmailHistory"].Rows[0]);
                        WriteAuditLogSentEmail(GetCustomerIDFromEmail(emailHistories.Tables["EmailHistory"].Rows[0]), (int)emailHistories.Tables["EmailHistory"].Rows[0]["ID"]);
                    }
                    catch (Exception ex)
                    {
                        allResult.Add(new Tuple<int, string, bool>(i, ex.ToString(), false));
                    }
                }

                // The proxy is restored after the loop; exceptions inside the loop are caught, so
                // the loop runs to completion.
                if (setProxyServer)
                {
                    GlobalProxySelection.Select = beforeSettingProxy;
                }
            }
            return allResult;
        }

        /// <summary>
        /// Empties the queue only; the settings, the CC/BCC lists and the error table are kept.
        /// </summary>
        public bool clear()
        {
            _opusEmails.Clear();
            return true;
        }

        /// <summary>
        /// Runs every check and records each failure under its own negative code, so several errors
        /// can be present at once. The out message holds "ok" or the text of the last failed check.
        /// Example: missing SMTP server and sender email record -2 and -4, and message holds the
        /// sender-email text.
        /// </summary>
        public bool checkSettings(out string message)
        {
            errors.Clear();

            message = "ok";
            if (_settings == 0)
            {
                message = Resources.OpusEmailService_MissingEmail;
                errors.Add(-1, message);
            }
            if (_smtpServer == "")
            {
                message = Resources.OpusEmailService_MissingSMTP;
                errors.Add(-2, message);
            }
            if (_sender == "")
            {
                message = Resources.OpusEmailService_MissingSenderName;
                errors.Add(-3, message);
            }
            if (_senderEmail == "")
            {
                message = Resources.OpusEmailService_MissingSenderEmail;
                errors.Add(-4, message);

            }
            if (_useVerification)
            {
                if (_username == "" || _password == "")
                {
                    message = Resources.OpusEmailService_MissingUserNamePassword;
                    errors.Add(-5, message);
                }
            }

            // The proxy server and port must be set together or not at all; a port with a blank
            // server, or a server with port 0, records code -6.
            if ((_proxyPort != 0 && string.IsNullOrWhiteSpace(_proxyServer)) ||
                (_proxyPort == 0 && !string.IsNullOrWhiteSpace(_proxyServer)))
            {
                message = Resources.OpusEmailService_MissingProxySettings;
                errors.Add(-6, message);
            }

            if (HasErrors())
            {

                return false;
            }
            return true;
        }

        public bool HasErrors()
        {
            return errors.Count > 0;
        }

        /// <summary>
        /// Used by Add; the message is discarded, but the errors table is still refreshed.
        /// </summary>
        private bool checkSettings()
        {
            string dummy = "";
            return checkSettings(out dummy);
        }
        public static bool checkEmailAddress(String address)
        {
            return Regex.IsMatch(address, @"^([\w-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([\w-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$");
        }

        /// <summary>
        /// Returns the live table, which the next checkSettings call clears and refills.
        /// </summary>
        public Hashtable GetErrors()
        {
            return errors;
        }

        /// <summary>
        /// Joins the error messages with "\n", in Hashtable enumeration order, which does not
        /// follow the code order.
        /// </summary>
        public string GetErrorsAsString()
        {
            StringBuilder s = new StringBuilder();
            IDictionaryEnumerator enumerator = errors.GetEnumerator();
            while(enumerator.MoveNext())
            {
                s.Append(enumerator.Value);
                s.Append("\n");
            }
            return s.ToString();
            
        }

        /// <summary>
        /// Returns the live list, so adding to it changes every message queued by later Add calls.
        /// </summary>
        public List<string> BCCAddresses
        {
            get { return bccMailAddresses; }
        }

        public List<string> CCAddresses
        {
            get { return ccMailAddresses; }
        }

        /// <summary>
        /// Only the customer ID and email ID are logged, both as given.
        /// </summary>
        private void WriteAuditLogSentEmail(int patientId, int emailId)
        {
            string text = string.Format("Sent e-mail PatientID {0}", patientId);
            WriteAuditLog(AuditEvent.SentEmail, text, patientId, emailId);
        }

        /// <summary>
        /// Writes the InsertEmail audit event with the attachment count in its text.
        /// </summary>
        private void WriteAuditLogCreatedEmail(int patientId, int emailId, int attachmentCount)
        {
            string text = string.Format("Insert e-mail PatientID {0} with {1} attachment(s)", patientId, attachmentCount);
            WriteAuditLog(AuditEvent.InsertEmail, text, patientId, emailId);
        }
        private void WriteAuditLog(AuditEvent auditEvent, string text, int patientId, int emailId)
        {            
            _audit.Log(auditEvent, text, patientId, emailId);
        }
    }
}
