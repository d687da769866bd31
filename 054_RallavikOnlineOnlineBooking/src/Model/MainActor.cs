using System.Runtime.Serialization;

namespace Rallavik.Online.OnlineBooking.Model
{
    /// <summary>
    /// Class for general Enterprise resources
    /// </summary>
    [DataContract]
    public class MainActor : IEntity<int>
    {
        /// <summary>
        /// Identity of the MainActor
        /// 
        /// Note: This is a database specific id of the actor
        /// </summary>
        [DataMember(Order = 0)] 
        public int Id { get; set; }

        /// <summary>
        /// Street adr line 1
        /// </summary>
        [DataMember(Order = 2)] 
        public string Address1 { get; set; }

        /// <summary>
        /// Street adr line 2
        /// </summary>
        [DataMember(Order = 3)] 
        public string Address2 { get; set; }

        /// <summary>
        /// City name
        /// </summary>
        [DataMember(Order = 4)]
        public string City { get; set; }

        /// <summary>
        /// Orders jump from 0 to 2; order 1 is unused in this contract.
        /// </summary>
        [DataMember(Order = 5)] 
        public string Email { get; set; }

        [DataMember(Order = 6)] 
        public string Mobile { get; set; }

        [DataMember(Order = 7)] 
        public string Home { get; set; }

        /// <summary>
        /// Zip code for the Patient / Guardian, relative to geographical location
        /// </summary>
        [DataMember(Order = 8)] 
        public string PostalCode { get; set; }

        /// <summary>
        /// Plain int with no enum shown; the meaning of its values is not defined here.
        /// </summary>
        [DataMember(Order = 9)] 
        public int ActorType { get; set; }

        /// <summary>
        /// Order 10 collides with the first member of derived contracts such as PersonV2.BirthDate
        /// and CompanyV2.Name; the serializer then orders by hierarchy.
        /// </summary>
        [DataMember(Order = 10)]
        public string WorkPhone { get; set; }

        /// <summary>
        /// Clears contact and address data only; Id and ActorType are kept so the record can still
        /// be referenced. Overrides must call this base method.
        /// </summary>
        public virtual void Anonymize()
        {
            Address1 = null;
            Address2 = null;
            PostalCode = null;
            City = null;
            Mobile = null;
            Home = null;
            Email = null;
            WorkPhone = null;
        }
    }
}
