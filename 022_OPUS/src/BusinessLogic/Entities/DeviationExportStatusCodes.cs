/*
 * Holds three single-letter string constants for deleted, new and modified statuses.
 */
namespace OPUS.BusinessLogic.Entities
{
    public class DeviationExportStatusCodes
    {
        public const string Deleted = "D";
        public const string New = "N";
        public const string Modified = "M";
    }
}
