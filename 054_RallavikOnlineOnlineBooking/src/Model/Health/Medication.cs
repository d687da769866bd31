/*
 * Names a medication that a declaration can reference, serialized by data contract.
 */
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Rallavik.Online.Infrastructure.Extensions;
using System.Resources;

namespace Rallavik.Online.OnlineBooking.Model.Health
{
    [DataContract]
    public class Medication : IEntity<int>
    {
        //Needed by DCS
        public Medication() { }

        /// <summary>
        /// Sets IsActive to true; the parameterless constructor leaves it false and Name null.
        /// </summary>
        public Medication(string name)
        {
            Name = name;
            IsActive = true;
        }

        [DataMember(IsRequired = true, Order = 1)]
        public int Id { get; set; }

        [DataMember(IsRequired = true, Order = 2)]
        public string Name { get; set; }

        [DataMember(IsRequired = true, Order = 3)]
        public bool IsActive { get; set; }

        
    }
}
