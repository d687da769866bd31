// For OpusEmailService: an e-mail attachment whose file name is carried UTF-8 encoded (for names that are long or not
// plain ASCII), with the given transfer encoding.
using System.IO;
using System.Net.Mail;
using System.Net.Mime;
using System.Text;

namespace OPUS.BusinessLogic.Helpers
{
    public static class AttachmentHelper
    {
        public static Attachment CreateAttachment(string attachmentFile, string displayName, TransferEncoding transferEncoding)
        {
            var attachment = new Attachment(attachmentFile, MediaTypeNames.Application.Octet);
            attachment.TransferEncoding = transferEncoding;
            attachment.NameEncoding = Encoding.UTF8;
            attachment.Name = string.IsNullOrEmpty(displayName) ? Path.GetFileName(attachmentFile) : displayName;
            return attachment;
        }
    }
}
