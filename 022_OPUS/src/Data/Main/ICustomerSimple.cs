// For its implementer CustomerSimple: the light customer view the program hands out (CustomerHandler.DataSimple).
using System;

namespace OPUS.Data.Main
{
    public interface ICustomerSimple
    {
        int ActorID { get; }
        int EconomicResp_ID { get; }
        int CustomerNumber { get; }
        string FirstName { get; }
        string LastName { get; }
        string DisplayedName { get; }
        string Address1 { get; }
        string Address2 { get; }
        string PostalCode { get; }
        string City { get; }
        string PersonalNo { get; }
        DateTime BirthDate { get; }
        string PasPersNr { get; }
        string Profession { get; }
    }
}
