/*
 * Dommel-mapped row that holds a row version and a clinician ID, stored in the RouteIdentifier
 * column.
 */
using Dapper.FluentMap.Dommel.Mapping;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    [DommelTable(Schema = "Rallavik", Name = "ClinicotronErrand")]
    public sealed class ClinicianSyncHeader
    {
        public byte[] RowVersion { get; set; }
        [DommelColumn(Name = "RouteIdentifier")]
        public int ClinicianId { get; set; }       
    }
}
