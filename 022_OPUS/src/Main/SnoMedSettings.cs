/*
 * Four setting keys, valued 0 to 3 by declaration order.
 */
namespace OPUS.Main
{
    public enum SnoMedSettings
    {
        Use,
        Server,
        Brukernavn,
        Passord
    }
}
