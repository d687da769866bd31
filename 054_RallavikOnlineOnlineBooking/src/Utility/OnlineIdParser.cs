using System;

namespace Rallavik.Online.OnlineBooking.Utility
{

    public static class OnlineIdParser
    {
        public static (int offlineContactId, Guid acuityId) ParseTwoPartsOnlineId(string twoPartsOnlineId)
        {
            var separatorIndex = twoPartsOnlineId.IndexOf('-');

            // An index of 0 or -1 rejects both a missing '-' and an empty number part before
            // Substring runs.
            if (separatorIndex <= 0)
            {
                throw new ArgumentException("Invalid online identifier: `" + twoPartsOnlineId + "`", nameof(twoPartsOnlineId));
            }

            var databaseIDStr = twoPartsOnlineId.Substring(0, separatorIndex);
            var acuityIDStr = twoPartsOnlineId.Substring(separatorIndex + 1);

            // A non-numeric or too-large number part throws here, unlike the GUID part.
            var databaseID = int.Parse(databaseIDStr);
            Guid.TryParse(acuityIDStr, out var acuityID);//Invalid or empty string will give empty guid value, which should be detectable by the API later on

            return (databaseID, acuityID);

        }
    }
}
