/*
 * Entities with an integer ID that is serialized first, at order 0.
 */
namespace Rallavik.Online.OnlineBooking.Model
{
	using System.Runtime.Serialization;

	public interface IEntity
	{
		[DataMember(Order = 0)]
		int ID { get; set; }
	}
}
