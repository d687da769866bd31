// A file attached to a remittance, dialogue or response message; the content travels base64 encoded inside the
// message XML.
using System;
using System.IO;

namespace OPUS.BusinessLogic.Entities
{
    public class Attachements
    {
        public string Description { get; set; }
        public DateTime IssueDate { get; set; }
        public string MsgType { get; set; }
        public string MimeType { get; set; }
        public string FileName { get; set; }
        public string Base64Container { get; set; }
        public byte[] DecodedAttachment { get; set; }
        public long FileSize { get; set; }
        public Guid? FileGuid { get; set; }

        /// <summary>
        /// Sets MimeType from the file name's extension.
        /// </summary>
        public void GetMimeType(string fileName)
        {
            MimeType = System.Web.MimeMapping.GetMimeMapping(fileName ?? "");
        }

        /// <summary>
        /// Reads the file and keeps its content both as bytes and base64 encoded.
        /// </summary>
        public void EncodeWithString(string path)
        {
            DecodedAttachment = File.ReadAllBytes(path);
            FileSize = DecodedAttachment.LongLength;
            Base64Container = Convert.ToBase64String(DecodedAttachment);
        }

        /// <summary>
        /// The attachment as a file for the file table; the name splits into title and type at the
        /// last dot.
        /// </summary>
        public FileData ConvertToFileData()
        {
            byte[] content = DecodedAttachment ?? (string.IsNullOrEmpty(Base64Container) ? new byte[0] : Convert.FromBase64String(Base64Container));
            string name = FileName ?? "";
            int dot = name.LastIndexOf('.');

            FileData file = new FileData();
            file.Comment = Description;
            file.CreationDate = IssueDate;
            file.FileItem = content;
            file.FileTitle = dot >= 0 ? name.Substring(0, dot) : name;
            file.FileType = dot >= 0 ? name.Substring(dot + 1) : "";
            file.Guid = FileGuid ?? Guid.Empty;
            return file;
        }

        /// <summary>
        /// Decodes the base64 content carried in the message into DecodedAttachment (006 ctrlMessageHeader, before saving).
        /// </summary>
        public void AttachmentDecoder()
        {
            if (!string.IsNullOrEmpty(Base64Container)) DecodedAttachment = Convert.FromBase64String(Base64Container);
        }

        /// <summary>
        /// Writes the decoded content to path (006 ctrlMessageHeader's save dialog).
        /// </summary>
        public void SaveAttachment(string path)
        {
            File.WriteAllBytes(path, DecodedAttachment ?? new byte[0]);
        }
    }
}
