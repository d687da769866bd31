/*
 * Plain entity holding an application's database language, culture and ID, its login system name
 * and a license profile kept as raw bytes.
 */
using System;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Entities.Orm
{
    public class Application : IEntity<int>
    {
        public int Id { get; set; }
        public int DatabaseLanguage { get; set; }
        public string DatabaseCulture { get; set; }
        public Guid DatabaseId { get; set; }
        public string LoginSystem { get; set; }
        public byte[] LicenseProfile { get; set; }
    }
}
