/*
 * Reads and saves setting values by ID. GetMessageSettings fetches a fixed group of four settings
 * plus a culture-dependent group in one query, taking each stored override or else the default,
 * and splits the rows into two lists. UpdateRegistrationSettings writes overrides into RegSetting,
 * the table the read query joins.
 */
using Rallavik.Online.OnlineBooking.Model.ArrivalRegistration;
using System.Collections.Generic;
using System.Linq;
namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class ArrivalRegistrationRepository : IArrivalRegistrationRepository
    {
        private IDbContext od;
        public ArrivalRegistrationRepository(IDbContext context)
        {
            od = context;
        }

        public (List<Setting> internalSettings, List<Setting> externalSettings) GetMessageSettings(string culture)
        {
            string messageSettingIds;
            // A null or unknown culture falls to the default branch, whose IDs repeat the fixed
            // four, so the second returned list comes back empty.
            switch (culture)
            {
                case "sv-SE":
                    messageSettingIds = "231, 232, 233, 239";
                    break;
                case "nb-NO":
                    messageSettingIds = "224, 225, 226, 237";
                    break;
                default:
                    messageSettingIds = "227, 228, 229, 238";
                    break;
            }

            // The LEFT JOIN keeps settings that have no RegSetting row; for those, Value is
            // DefaultValue and IsDefault is 1.
            string query = @"
SELECT s.SettingID AS ID,
       COALESCE(rs.SettingValue, s.DefaultValue) AS Value,
	   CASE WHEN rs.SettingValue IS NULL THEN 1 ELSE 0 END AS IsDefault
  FROM dbo.Setting s
       LEFT JOIN dbo.RegSetting rs
	     ON s.SettingID = rs.Setting_ID
WHERE SettingID IN (227, 228, 229, 238, + " + messageSettingIds +
@")
ORDER BY SettingID ASC;
            ";
            Setting[] settings = od.Query<Setting>(query).ToArray();

            var messageSettings = new List<Setting>(4);
            var registrationSettings = new List<Setting>(4);
            foreach (var setting in settings)
            {
                // The fixed four IDs go into the first tuple element; for sv-SE, rows 231, 232,
                // 233 and 239 end up in the second.
                if (setting.ID == 227 || setting.ID == 228 || setting.ID == 229 || setting.ID == 238)
                {
                    messageSettings.Add(setting);
                }
                else
                {
                    registrationSettings.Add(setting);
                }
            }

            return (messageSettings, registrationSettings);
        }

        public void UpdateRegistrationSettings(IEnumerable<Setting> settings)
        {
            // MERGE updates the override row for an existing Setting_ID or inserts one, with @ID
            // and @Value matching each Setting's ID and Value.
            od.Execute(@"
MERGE INTO dbo.RegSetting AS Target
USING(VALUES (@ID, @Value)) AS Source(Setting_ID, SettingValue)
ON Target.Setting_ID = Source.Setting_ID
WHEN MATCHED THEN
    UPDATE SET SettingValue = Source.SettingValue
WHEN NOT MATCHED THEN
    INSERT (Setting_ID, SettingValue)
    VALUES (Source.Setting_ID, Source.SettingValue);", settings);
        }
    }
}
