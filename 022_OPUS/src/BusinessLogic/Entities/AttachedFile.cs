/*
 * Pairs a file name with its raw bytes, holding no other logic.
 */
namespace OPUS.BusinessLogic.Entities
{
    public class AttachedFile
    {
        public string FileName { get; set; }
        public byte[] FileData { get; set; }
    }
}
