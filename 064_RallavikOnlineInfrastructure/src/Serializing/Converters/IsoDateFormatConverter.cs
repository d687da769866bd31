using Newtonsoft.Json.Converters;

namespace Rallavik.Online.Infrastructure.Serializing.Converters
{
    /// <summary>
    /// Writes and reads a date as an ISO 8601 calendar date ("2024-03-01"), without the time of day (for
    /// 054's SocialInsuranceOfficePatientDTO, whose dates are days).
    /// </summary>
    public class IsoDateFormatConverter : IsoDateTimeConverter
    {
        public IsoDateFormatConverter()
        {
            DateTimeFormat = "yyyy-MM-dd";
        }
    }
}
