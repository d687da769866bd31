/*
 * Entity for one row of version data: application and database versions, a revision date kept as
 * text, major, minor, build and revision parts, a status byte and a lock flag.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Entities.Orm
{
    public class DbGenerate : IEntity<int>
    {
        public int Id { get; set; }
        public short ApplicationVer { get; set; }
        public short DatabaseVersion { get; set; }
        public string RevisionDate { get; set; }
        public byte Major { get; set; }
        public byte Minor { get; set; }
        public short Build { get; set; }
        public short Revision { get; set; }
        public byte Status { get; set; }
        public bool Locked { get; set; }
    }
}
