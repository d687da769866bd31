/*
 * Strategy returning a string for a culture, optionally given a record status.
 */
namespace Rallavik.Online.OnlineBooking.Model.Journal
{
    public interface IJournalGroupStrategy
    {
        string Execute(string recordStatus, string culture);
        string Execute(string culture);
    }
}
