/*
 * Maps DbGenerate properties to columns, renaming the id and version fields, for example
 * ApplicationVer to AppVer and DatabaseVersion to DBVer. Major, Minor, Build, Revision, Status and
 * Locked keep names equal to their columns. No table name is set here.
 */
using Dapper.FluentMap.Dommel.Mapping;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Mappings
{
    public class DbGenerateMap : DommelEntityMap<DbGenerate>
    {
        public DbGenerateMap()
        {
            Map(x => x.Id).ToColumn("DBGenerateID", false);
            Map(x => x.ApplicationVer).ToColumn("AppVer", false);
            Map(x => x.DatabaseVersion).ToColumn("DBVer", false);
            Map(x => x.RevisionDate).ToColumn("RevDate", false);
            Map(x => x.Major).ToColumn("Major", false);
            Map(x => x.Minor).ToColumn("Minor", false);
            Map(x => x.Build).ToColumn("Build", false);
            Map(x => x.Revision).ToColumn("Revision", false);
            Map(x => x.Status).ToColumn("Status", false);
            Map(x => x.Locked).ToColumn("Locked", false);
        }
    }
}
