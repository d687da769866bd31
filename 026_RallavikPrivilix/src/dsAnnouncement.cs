// DataFilter names the announcement DataSet by the service host's namespace (Rallavik.Service): it is 022's
// OPUS.Data.Main.dsAnnouncement, which the program's InsertAnnouncement/UpdateAutoAnnouncements take.
namespace Rallavik.Service
{
    public class dsAnnouncement : OPUS.Data.Main.dsAnnouncement
    {
    }
}
