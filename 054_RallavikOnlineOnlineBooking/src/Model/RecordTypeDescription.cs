using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// Record type information such as: 
    /// BC ( used in customer record to indicate the category of the record, local bounce check  ) or 
    /// HS ( used in the database to indicate a holiday/weekend )
    /// </summary>
    public class RecordTypeDescription
    {
        /// <summary>
        /// The numeric representation of the record type from the database
        /// </summary>
        public short RecordTypeCode { get; set; }

        /// <summary>
        /// specific language 
        /// </summary>
        public SupportedLanguage Language { get; set; }

        /// <summary>
        /// Category of the record type
        /// </summary>
        public string Category { get; set; }

        /// <summary>
        /// Description of the record type
        /// </summary>
        public string Description { get; set; }
    }

}
