using System.Globalization;

namespace Rallavik.Online.OnlineBooking.Model
{
    public static class ClinicHelper
    {
        /// <summary>
        /// The clinic (business actor) id in an online clinic id of the form "ActorId-DatabaseId",
        /// e.g. 42 from "42-7c9e..."; null when the text does not start with a number.
        /// </summary>
        public static int? GetClinicID(string clinicId)
        {
            if (string.IsNullOrWhiteSpace(clinicId)) return null;
            var dash = clinicId.IndexOf('-');
            var actor = dash < 0 ? clinicId : clinicId.Substring(0, dash);
            return int.TryParse(actor, NumberStyles.Integer, CultureInfo.InvariantCulture, out var id) ? id : null;
        }
    }
}
