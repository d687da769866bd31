/*
 * Maps Patient to the Patient table, keyed by ActorID like the clinic and clinician maps.
 * PersonalIdentification is read from DisplayedPersonalNo.
 */
using Dapper.FluentMap.Dommel.Mapping;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Mappings
{
    public class PatientMap : DommelEntityMap<Patient>
    {
        public PatientMap()
        {
            ToTable("Patient");
            Map(x => x.Id).ToColumn("ActorID", false);
            Map(x => x.FirstName).ToColumn("FirstName", false);
            Map(x => x.LastName).ToColumn("LastName", false);
            Map(x => x.DisplayedName).ToColumn("DisplayedName", false);
            Map(x => x.PersonalIdentification).ToColumn("DisplayedPersonalNo", false);
            Map(x => x.BirthDate).ToColumn("BirthDate", false);
        }
    }
}
