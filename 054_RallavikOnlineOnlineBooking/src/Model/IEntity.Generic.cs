namespace Rallavik.Online.OnlineBooking.Model
{
    using System.Runtime.Serialization;

    /// <summary>
    /// Designates classes that should map to a table in a Firebird database.
    /// </summary>
    public interface IEntity<T>
    {
        /// <summary>
        /// Generic key type. Order 0 puts the Id first.
        /// </summary>
        [DataMember(Order = 0)]
        T Id { get; set; }
    }
}
