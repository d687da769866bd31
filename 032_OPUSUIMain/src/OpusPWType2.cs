/*
 * Employee and Business as bit values 1 and 2, the same values OpusPWType gives them.
 */
namespace OPUS.UI.Main
{
    public enum OpusPWType2
    {
        Employee = 1,
        Business = Employee * 2
    }
}
