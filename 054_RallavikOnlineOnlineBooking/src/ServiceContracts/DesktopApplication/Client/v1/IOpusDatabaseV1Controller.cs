/*
 * CRUD contract for RallavikDatabase records keyed by Guid. Creation returns nothing, while
 * PutDatabase takes a RallavikDatabaseDiff and returns the resulting database.
 */
using System;

namespace Rallavik.Online.OnlineBooking.ServiceContracts.DesktopApplication.Client.v1;
public interface IOpusDatabaseV1Controller
{
    System.Collections.Generic.IList<Model.RallavikDatabase> GetAllDatabases();
    Model.RallavikDatabase GetDatabase(Guid id);
    void PostDatabase(Model.RallavikDatabase pOpusDatabase);
    Model.RallavikDatabase PutDatabase(Model.RallavikDatabaseDiff opusDatabaseDiff);
    void DeleteDatabase(Guid id);
}
