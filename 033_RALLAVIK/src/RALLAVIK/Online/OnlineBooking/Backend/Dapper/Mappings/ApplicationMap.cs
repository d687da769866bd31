/*
 * Maps Application properties to their database columns for Dapper.FluentMap with Dommel, renaming
 * some of them, such as Id to ApplicationID. No table name is set here.
 */
using Dapper.FluentMap.Dommel.Mapping;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Mappings
{
    public class ApplicationMap : DommelEntityMap<Application>
    {
        public ApplicationMap()
        {
            // The false argument turns off case-sensitive matching of the column name. The other
            // ToColumn calls in these maps pass it as well.
            Map(x => x.Id).ToColumn("ApplicationID", false);
            Map(x => x.DatabaseLanguage).ToColumn("DBLanguage", false);
            Map(x => x.DatabaseCulture).ToColumn("DBCulture", false);
            Map(x => x.DatabaseId).ToColumn("DatabaseId", false);
            Map(x => x.LoginSystem).ToColumn("LoginSystem", false);
            Map(x => x.LicenseProfile).ToColumn("LicenseProfile", false);
        }
    }
}
