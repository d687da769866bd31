/*
 * Fluent Dommel maps that tie the Clinician and Clinic entities to the Employee and Business
 * tables, so that Dommel's Select and Get calls on these types read the right columns. Wherever a
 * property name differs from its column, the rename is made here.
 */
using Dapper.FluentMap.Dommel.Mapping;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Mappings
{
    public class ClinicianMap : DommelEntityMap<Clinician>
    {
        public ClinicianMap()
        {
            ToTable("Employee");

            // Both entities key on the ActorID column, so an entity Id is an actor identifier in
            // either table.
            Map(x => x.Id).ToColumn("ActorID");
            Map(x => x.DisplayedName).ToColumn("DisplayedName");
            Map(x => x.FirstName).ToColumn("FirstName");
            Map(x => x.LastName).ToColumn("LastName");
            Map(x => x.Title).ToColumn("Title");
            Map(x => x.Active).ToColumn("Active");
        }   
    }

    public class ClinicMap : DommelEntityMap<Clinic>
    {
        public ClinicMap()
        {
            ToTable("Business");

            Map(x => x.Id).ToColumn("ActorID");
            Map(x => x.Name).ToColumn("CompanyName");
            Map(x => x.ClinicNumber).ToColumn("ClinicNo");
            Map(x => x.Profession).ToColumn("Profession");
            Map(x => x.Address1).ToColumn("Address1");
            Map(x => x.Address2).ToColumn("Address2");
            Map(x => x.Postalcode).ToColumn("PostalCode");
            Map(x => x.City).ToColumn("City");
            Map(x => x.Home).ToColumn("Home");
            Map(x => x.Work).ToColumn("Work");
            Map(x => x.Mobile).ToColumn("Mobile");
            Map(x => x.Email).ToColumn("Email");
            // ExternalId is stored in the EMailExtraNet column; if either the property or the
            // column is renamed, this line must change too.
            Map(x => x.ExternalId).ToColumn("EMailExtraNet");
            Map(x => x.OrganizationNumber).ToColumn("OrgNo");
        }   
    }
}
