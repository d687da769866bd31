/*
 * Two states, Filter and Normal; Filter, being 0, is the default.
 */
namespace OPUS.UI.Main
{
    public enum FilterStatus
    {
        Filter,
        Normal
    }
}
