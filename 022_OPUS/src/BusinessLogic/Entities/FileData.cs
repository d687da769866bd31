/*
 * Holds a stored file's bytes and metadata and converts it into an Attachements object, joining
 * title and type into the file name and Base64-encoding the bytes.
 */
using System;

namespace OPUS.BusinessLogic.Entities
{
    /// <summary>
    /// Entity for structuering files that is stored in database
    /// </summary>
    public class FileData
    {
        public string Comment { get; set; }
        public DateTime CreationDate { get; set; }
        public long DentalRecordID { get; set; }
        public string FileAuthor { get; set; }
        public byte[] FileItem { get; set; }
        public string FileTitle { get; set; }
        public string FileType { get; set; }
        public Guid Guid { get; set; }
        public bool ReadOnly { get; set; }

        /// <summary>
        /// Joins the title and the filetype into one string
        /// </summary>
        /// <returns></returns>
        public string GetFullName()
        {
            // Title "report" and type "pdf" give "report.pdf"; a null part becomes empty, so a
            // missing type yields "report.".
            return FileTitle + "." + FileType;
        }

        public Attachements ConvertToAttachements()
        {
            Attachements att = new Attachements();

            att.Description = Comment;
            att.IssueDate = CreationDate;
            att.DecodedAttachment = FileItem;
            att.FileName = GetFullName();
            att.MsgType = "A";
            att.GetMimeType(att.FileName);
            // FileItem must not be null here, since Convert.ToBase64String throws
            // ArgumentNullException on null.
            att.Base64Container = Convert.ToBase64String(FileItem);

            return att;
        }
    }
}
