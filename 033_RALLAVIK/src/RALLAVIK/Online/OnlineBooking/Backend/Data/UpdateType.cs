/*
 * Values are implicit: Insert is 0, Delete is 1 and Update is 2. default(UpdateType) is Insert,
 * and reordering the members changes their values.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    public enum UpdateType
    {
        Insert,
        Delete,
        Update,
    }
}
