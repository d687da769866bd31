/*
 * One journal line: a tooth number, an optional surface and fee, and free text.
 */
namespace OPUS.BusinessLogic.Entities
{
    public class JournalRecord
    {
        public int ID { get; set; }
        public short Tooth { get; set; }
        public int? Surface { get; set; }
        public string Text { get; set; }
        public double? Fee { get; set; }
    }
}
