/*
 * Tells Dapper.FluentMap and Dommel how ClinicianV2 is stored in the Employee table. Its nested
 * address and contact objects are flattened onto columns of that row.
 */
using Rallavik.Online.OnlineBooking.Model.Orm;
using Dapper.FluentMap.Dommel.Mapping;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Mappings
{
    public class ClinicianV2Map : DommelEntityMap<ClinicianV2>
    {
        public ClinicianV2Map()
        {
            // Employee is the table DbUtils.ActiveClinicianExists checks, keyed by ActorID.
            ToTable("Employee");
            Map(x => x.Id).ToColumn("ActorID", false);
            Map(x => x.DisplayedName).ToColumn("DisplayedName", false);
            Map(x => x.FirstName).ToColumn("FirstName", false);
            Map(x => x.LastName).ToColumn("LastName", false);
            Map(x => x.Title).ToColumn("Title", false);
            Map(x => x.Active).ToColumn("Active", false);
            // Address hangs directly off ClinicianV2 here, not under ContactInformation as in
            // ClinicV2Map, yet it uses the same column names.
            Map(x => x.Address.Address1).ToColumn("Address1", false);
            Map(x => x.Address.Address2).ToColumn("Address2", false);
            Map(x => x.Address.PostalCode).ToColumn("PostalCode", false);
            Map(x => x.Address.City).ToColumn("City", false);
            Map(x => x.ContactInformation.HomePhone).ToColumn("Home", false);
            Map(x => x.ContactInformation.WorkPhone).ToColumn("Work", false);
            Map(x => x.ContactInformation.MobilePhone).ToColumn("Mobile", false);
            Map(x => x.ContactInformation.Email).ToColumn("Email", false);
            Map(x => x.Initials).ToColumn("Initials", false);
            // SSN and HPR don't match their column names, DisplayPersonalNumber and ProviderId, so
            // these two lines are what links them.
            Map(x => x.SSN).ToColumn("DisplayPersonalNumber", false);
            Map(x => x.HPR).ToColumn("ProviderId", false);
        }
    }
}
