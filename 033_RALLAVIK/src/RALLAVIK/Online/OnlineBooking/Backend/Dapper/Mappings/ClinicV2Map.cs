/*
 * Tells Dapper.FluentMap and Dommel how ClinicV2 is stored in the Business table. Its nested
 * contact, address and invoicing objects are flattened onto columns of the same row, so one row
 * fills the whole object graph.
 */
using Rallavik.Online.OnlineBooking.Model.Orm;
using Dapper.FluentMap.Dommel.Mapping;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Mappings
{
    public class ClinicV2Map : DommelEntityMap<ClinicV2>
    {
        public ClinicV2Map()
        {
            // Business is the table DbUtils.ActiveClinicExists queries, and ActorID is the id
            // column in both places.
            ToTable("Business");
            Map(x => x.Id).ToColumn("ActorID", false);
            Map(x => x.Name).ToColumn("CompanyName", false);
            Map(x => x.Profession).ToColumn("Profession", false);
            Map(x => x.ClinicNumber).ToColumn("ClinicNo", false);
            Map(x => x.ContactInformation.HomePhone).ToColumn("Home", false);
            Map(x => x.ContactInformation.WorkPhone).ToColumn("Work", false);
            Map(x => x.ContactInformation.MobilePhone).ToColumn("Mobile", false);
            Map(x => x.ContactInformation.Email).ToColumn("Email", false);
            Map(x => x.ContactInformation.Address.Address1).ToColumn("Address1", false);
            Map(x => x.ContactInformation.Address.Address2).ToColumn("Address2", false);
            Map(x => x.ContactInformation.Address.PostalCode).ToColumn("PostalCode", false);
            Map(x => x.ContactInformation.Address.City).ToColumn("City", false);
            Map(x => x.InvoicingInfo.OrganizationNumber).ToColumn("OrgNo", false);
            // CompanyName also feeds Name above, so both properties carry the same column value.
            Map(x => x.InvoicingInfo.OrganizationName).ToColumn("CompanyName", false);
            Map(x => x.InvoicingInfo.AccountNumber).ToColumn("AccountNumber", false);
            // ExternalId is read from and written to the EMailExtraNet column.
            Map(x => x.ExternalId).ToColumn("EMailExtraNet", false);
        }
    }
}
