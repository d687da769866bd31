/*
 * Holds a file's GUID, numeric type, name, raw bytes and separate file type and title, with no
 * logic.
 */
using System;

namespace OPUS.BusinessLogic.Entities.Sjukra
{
    public class SjukraFile
    {
        public Guid FileItem_GUID { get; set; }
        public int Type { get; set; }
        public string FileName { get; set; }
        public byte[] FileItemBytes { get; set; }
        public string FileItemFileType { get; set; }
        public string FileItemFileTitle { get; set; }
    }
}
